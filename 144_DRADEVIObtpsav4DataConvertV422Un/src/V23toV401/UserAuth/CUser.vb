' Converts V23 user records to V401: user-info collections, single users, and the auth user
' setting, type counter and size counter parts. Each method hands its arguments unchanged to the
' DataConvertV401 V23toV401 CUser converter of the same name and returns its result, so this class
' holds no logic or state of its own.
Imports DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401
Namespace V23toV401.UserAuth
    Public Class CUser


        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As v4.DataObjectV401.Device.UserAuth.CUserInfoCollection
            Return v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As v4.DataObjectV401.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' intStartIndex and the returned Integer pass through untouched; no index arithmetic
            ' is done here.
            Return v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal, unlike the setting and counter methods below, so a replacement made by
        ''' the converter does not reach the caller's variable; rely on the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV401.Device.UserAuth.CUserInfo) As v4.DataObjectV401.Device.UserAuth.CUserInfo
            Return v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting) As v4.DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting
            Return v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        ''' <summary>
        ''' These are the same counter types as in CTrack, but they are routed to the CUser
        ''' converter rather than the CTrack one.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter
            Return v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter
            Return v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
