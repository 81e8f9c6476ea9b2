' Converts user registration data from V2.3 to V3.0 objects by forwarding each call, arguments
' unchanged, to the same-named method of DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser. The
' collection methods either build a fresh V3.0 collection or move items into an existing one from
' a start index. The other methods convert a single user, its authentication setting, and its type
' and size counters. No state is kept here, so calls may come in any order.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV30.UserAuth
Public Class CUser
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection) As DataObjectV30.Device.UserAuth.CUserInfoCollection
        Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV30.Device.UserAuth.CUserInfoCollection, _
        ByVal intStartIndex As Integer) As Integer
        ' The returned Integer comes from the V3.0 converter untouched, and intStartIndex is not
        ' checked here.
        Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByVal here, so a replacement object assigned to it further down cannot reach the
    ''' caller. Rely on the returned user.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV30.Device.UserAuth.CUserInfo) As DataObjectV30.Device.UserAuth.CUserInfo
        Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)
    End Function
End Class
End Namespace
