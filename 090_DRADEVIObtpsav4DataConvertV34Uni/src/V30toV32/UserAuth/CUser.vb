' Turns V30 user-auth user information and its settings and counters into V32 objects. Every
' method is a direct pass-through to the same-named CUser member under
' DataConvertV32.UnityToUnity, so behaviour on null, empty or failing input is decided there. The
' counter converters belong to the user converter and are separate from CTrack's counters.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter

Namespace V30toV32.UserAuth
Public Class CUser


    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
        ' The call is written in full because a plain CUser inside this class refers to the class
        ' itself and would recurse.
        Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CUser.CreateCollection(sourceList)
    End Function

    ''' <summary>
    ''' destList is ByRef, so a new collection that the target assigns through a ByRef parameter of
    ''' its own reaches the caller. The start index and the returned Integer pass through unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                   ByRef destList As CUserInfoCollection, _
                                   ByVal intStartIndex As Integer) As Integer

        Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByVal, so read the returned CUserInfo; the caller's variable is never replaced.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo) As CUserInfo
        Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CUser.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal objV30AuthUserSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef objV32AuthUserSetting As CAuthUserSetting) As CAuthUserSetting
        Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CUser.ConvertAuthUserSetting(objV30AuthUserSetting, objV32AuthUserSetting)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal objV30UserTypeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef objV32UserTypeCounter As CTypeCounter) As CTypeCounter
        Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CUser.ConvertTypeCounter(objV30UserTypeCounter, objV32UserTypeCounter)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal objV30UserSizeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef objV32UserSizeCounter As CSizeCounter) As CSizeCounter
        Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CUser.ConvertSizeCounter(objV30UserSizeCounter, objV32UserSizeCounter)
    End Function
End Class
End Namespace
