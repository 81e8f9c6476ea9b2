' Converts user data from V53 to V23 in two hops, V53 to V30 and then V30 to V23. This covers user
' collections, single users, user settings, and type and size counters. oAppOption is passed only
' to the first hop, and the V30 to V23 calls never receive it. Anything it influences must
' therefore be settled during V53 to V30. Each method is stateless and independent of the others.
Imports System


Namespace V53toV23.UserAuth
    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            ' The V30 intermediate collection is fully built before the second hop turns it into
            ' the V23 collection that is returned.
            Dim paramV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            Dim returnV23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(paramV30)

            Return returnV23
        End Function


        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByRef destList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Int32, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Int32
            ' Uses the same first hop as CreateCollection, but the second hop places the result
            ' into the caller's destList starting at intStartIndex. The returned Int32 comes
            ' straight from that second hop.
            Dim paramV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            Dim returnInt32 As Int32 = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(paramV30, destList, intStartIndex)

            Return returnInt32
        End Function

        ''' <summary>
        ''' dest is ByVal, so the caller should rely on the returned object rather than on its own
        ''' variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.UserAuth.CUserInfo
            Dim paramV30 As v3.DataObjectV30.Device.UserAuth.CUserInfo = V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)
            Dim returnV23 As v2.DataObjectV23.Device.UserAuth.CUserInfo = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(paramV30, dest)

            Return returnV23
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            ' The first hop receives Nothing as its destination and so always works on a new V30
            ' settings object; the caller's dest is used only by the second hop.
            Dim paramV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)
            Dim returnV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(paramV30, dest)

            Return returnV23
        End Function
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            ' The counter conversions take no oAppOption, and in both hops they use CUser's own
            ' counter methods rather than CTrack's.
            Dim paramV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V53toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Dim returnV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(paramV30, dest)

            Return returnV23
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim paramV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V53toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Dim returnV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(paramV30, dest)

            Return returnV23
        End Function
    End Class

End Namespace
