' Converts user-authentication data from V53 to V20: authentication settings and domain
' information, usage tracking records and counters, and user records with their settings. Every
' method chains the same three stages: V53 to V30, V30 to V23, then V23 to V20. The item-level
' methods pass Nothing as the target to the earlier stages, so only the last stage touches a
' caller-supplied object. Options such as IsNeedTrack and oAppOption reach only the first stage.
' The Move methods build a complete intermediate collection before the final stage moves it into
' the destination list.
Namespace V53toV20.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v2.DataObject.Device.UserAuth.CAuthSetting
            ' IsNeedTrack affects only the V53-to-V30 stage. Unlike the weekly-timer converter,
            ' dest is not created here when it is Nothing, so a missing target is left to the
            ' V23-to-V20 converter to handle.
            Dim v23 As v2.DataObjectV23.Device.UserAuth.CAuthSetting = DataConvertV69.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(DataConvertV69.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(v23, dest)
        End Function


        Public Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' There is no target parameter, so each stage's result is the only input to the next,
            ' and the V20 object is whatever the final stage returns.
            Dim v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DataConvertV69.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(DataConvertV69.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertList(source))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(v23)
        End Function

    End Class
    Public Class CTrack

        ''' <summary>
        ''' Converts a whole V53 track collection. The intermediate V30 and V23 collections exist
        ''' only within this call.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection
            Dim v23 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = DataConvertV69.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DataConvertV69.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(v23)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The first two stages use CreateCollection rather than a move, so the full source
            ' becomes a new V23 collection before anything is written to destList.
            Dim v23 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = DataConvertV69.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DataConvertV69.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList))
            ' destList and intStartIndex are handed straight to the final stage, and its integer
            ' result is returned unchanged. Because destList is ByRef, a replacement list made
            ' there reaches the caller.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(v23, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo
            ' dest is ByVal here, so if the final stage replaces the target object, the caller's
            ' variable keeps its old reference. Callers should rely on the return value.
            Dim v2Data As v2.DataObjectV23.Device.UserAuth.CTrackInfo = DataConvertV69.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(DataConvertV69.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(v2Data, dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            ' Track settings follow the item pattern: they are converted through V30 and V23 with
            ' no target, then written into dest by the final stage.
            Dim v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = DataConvertV69.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(DataConvertV69.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(v23, dest)
        End Function

        Public Shared Function ConvertTypeCounter(source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' This uses the CTrack stage converters. CUser has its own ConvertTypeCounter with the
            ' same parameter types, which goes through the CUser stage converters instead.
            Dim v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DataConvertV69.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(DataConvertV69.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(v23, dest)
        End Function

        Public Shared Function ConvertSizeCounter(source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            ' Works like ConvertTypeCounter but for size counters, again through the CTrack stage
            ' converters.
            Dim v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DataConvertV69.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(DataConvertV69.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(v23, dest)
        End Function
    End Class

    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.CUserInfoCollection
            ' oAppOption is given only to the V53-to-V30 stage; the V30-to-V23 and V23-to-V20
            ' stages never see it.
            Dim v23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = DataConvertV69.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DataConvertV69.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(v23)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' As in CTrack.MoveCollection, the source is first turned into a complete V23
            ' collection, with oAppOption applied only in the first stage.
            Dim v23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = DataConvertV69.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DataConvertV69.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(v23, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.CUserInfo
            ' dest is ByVal, as in CTrack.ConvertItem. Only the return value is sure to reflect a
            ' target that the final stage creates or replaces.
            Dim v2Data As v2.DataObjectV23.Device.UserAuth.CUserInfo = DataConvertV69.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(DataConvertV69.UnityToUnity.V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(v2Data, dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            ' Converts the user's authentication settings. oAppOption affects only the first
            ' stage, and because dest is ByRef, any replacement made by the final stage reaches
            ' the caller.
            Dim v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV69.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(DataConvertV69.UnityToUnity.V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(v23, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' Routes through the CUser stage converters, which are separate from the CTrack ones
            ' used for the same counter types.
            Dim v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DataConvertV69.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(DataConvertV69.UnityToUnity.V53toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(v23, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DataConvertV69.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(DataConvertV69.UnityToUnity.V53toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(v23, dest)
        End Function


    End Class

End Namespace
