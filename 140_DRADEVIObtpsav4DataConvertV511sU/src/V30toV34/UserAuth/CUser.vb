
' Converts V3.0 user records, their collections, per-user authentication settings and the type and
' size counters into V3.4 objects, each by one direct call to the DataConvertV34 converter. The
' class keeps no state, so calls are independent of one another. The counter methods take the same
' types as those in the CTrack class of this namespace but forward to the CUser converter rather
' than CTrack's.
Namespace V30toV34.UserAuth
    ''' <summary>
    ''' Forwards to the v4 DataConvertV34 class of the same name.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Returns a new V3.4 user collection. MoveCollection is the variant that takes an existing
        ''' destination and a start index.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV34.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is ByRef, so a target that replaces the collection updates the caller's
        ''' variable. The returned Integer is passed through unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByRef destList As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV34.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal, so a new object created by the target comes back only through the return
        ''' value, never through the caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo) As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV34.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' The ByRef destination lets the target hand back a new authentication-setting object
        ''' through the caller's variable as well as the result.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal objV30AuthUserSetting As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef objV34AuthUserSetting As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting) As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV34.UserAuth.CUser.ConvertAuthUserSetting(objV30AuthUserSetting, objV34AuthUserSetting)
        End Function

        ''' <summary>
        ''' These counter converters have the same shape as the CTrack ones, but the call is routed
        ''' to the user converter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal objV30UserTypeCounter As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef objV34UserTypeCounter As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV34.UserAuth.CUser.ConvertTypeCounter(objV30UserTypeCounter, objV34UserTypeCounter)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal objV30UserSizeCounter As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef objV34UserSizeCounter As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV34.UserAuth.CUser.ConvertSizeCounter(objV30UserSizeCounter, objV34UserSizeCounter)
        End Function

    End Class
End Namespace
