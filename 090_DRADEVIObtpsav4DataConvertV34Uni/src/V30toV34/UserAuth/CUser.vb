' Converts V3.0 user-info data to V3.4 in two chained steps, V30toV40 then V40toV34. There is one
' wrapper for each kind of object: user collections, single users, the auth-user setting and the
' type and size counters. Each wrapper returns the second step's result. The first step gets
' Nothing or no destination at all, so the caller's objects reach only the second step.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter

Namespace V30toV34.UserAuth
    ''' <summary>
    ''' V3.0 data reaches V3.4 through V4.0: the V30toV40 step, then this part's V40toV34 step.
    ''' </summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
            ' The V4.0 user collection from the first CreateCollection is the only input to the
            ' second.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' MoveCollection runs only in the second step; the first converts all of sourceList,
            ' and destList and intStartIndex then apply to that V4.0 result.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo) As CUserInfo
            ' dest is ByVal, so the caller's reference never changes here; the returned CUserInfo
            ' is the result.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal objV30AuthUserSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef objV34AuthUserSetting As CAuthUserSetting) As CAuthUserSetting
            ' objV34AuthUserSetting, ByRef, is given only to the V40toV34 step.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.ConvertAuthUserSetting(objV30AuthUserSetting, Nothing), objV34AuthUserSetting)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal objV30UserTypeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef objV34UserTypeCounter As CTypeCounter) As CTypeCounter
            ' objV34UserTypeCounter, ByRef, likewise reaches only the second step.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.ConvertTypeCounter(objV30UserTypeCounter, Nothing), objV34UserTypeCounter)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal objV30UserSizeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef objV34UserSizeCounter As CSizeCounter) As CSizeCounter
            ' Size counters follow the same two-step path, ending the set of wrappers.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.ConvertSizeCounter(objV30UserSizeCounter, Nothing), objV34UserSizeCounter)
        End Function
    End Class
End Namespace
