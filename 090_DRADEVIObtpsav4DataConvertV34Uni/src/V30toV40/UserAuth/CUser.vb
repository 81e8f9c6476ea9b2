' Exposes the V3.0-to-V4.0 CUser conversions in this assembly: user-info collections and items,
' the auth-user setting, and the type and size counters. Each method returns the value of one
' DataConvertV40 call made with its own arguments.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Namespace V30toV40.UserAuth
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV40.
    ''' </summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is ByRef and intStartIndex goes through unchanged. The returned integer is the
        ''' one DataConvertV40 gives back.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal, so changes the callee makes to the object are visible to the caller, but
        ''' a replacement of it is not. Use the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo) As CUserInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal objV30AuthUserSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef objV40AuthUserSetting As CAuthUserSetting) As CAuthUserSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.ConvertAuthUserSetting(objV30AuthUserSetting, objV40AuthUserSetting)
        End Function

        ''' <summary>
        ''' Calls the CUser counterpart in DataConvertV40, not CTrack's, even though CTrack in this
        ''' assembly offers a method with the same parameter types.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal objV30UserTypeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef objV40UserTypeCounter As CTypeCounter) As CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.ConvertTypeCounter(objV30UserTypeCounter, objV40UserTypeCounter)
        End Function

        ''' <summary>
        ''' Like ConvertTypeCounter, this forwards to the CUser class in DataConvertV40 rather than
        ''' to CTrack's size-counter method.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal objV30UserSizeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef objV40UserSizeCounter As CSizeCounter) As CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CUser.ConvertSizeCounter(objV30UserSizeCounter, objV40UserSizeCounter)
        End Function
    End Class
End Namespace
