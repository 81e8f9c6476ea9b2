
' Converts V4.0 user records, user collections, and the auth-user setting and counter parameters
' into the V3.2 types under the v3 DataObjectV32 namespace. Every method forwards to the
' same-named method in DataConvertV40's V40toV32.UserAuth.CUser with the same arguments and
' returns its result directly. Checks, defaults and errors all belong to that target. The class
' keeps no fields, so calls do not depend on each other or on their order.
Namespace V40toV32.UserAuth
    ''' <summary>
    ''' Forwards to the v4 DataConvertV40 class of the same name.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Builds a V3.2 user collection from the whole source list. A Nothing or empty list is not
        ''' screened here.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection) As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is ByRef, so a collection that the target replaces it with is seen by the
        ''' caller. intStartIndex is forwarded as given, with no bounds check, and the Integer comes
        ''' straight from the target.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, ByRef destList As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal. The target may populate the passed object, but it cannot hand the caller
        ''' a different instance through this parameter, so use the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo, ByVal dest As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo) As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' objV32AuthUserSetting is ByRef, so a new object assigned by the target replaces the
        ''' caller's reference.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal objV40AuthUserSetting As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, ByRef objV32AuthUserSetting As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting) As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertAuthUserSetting(objV40AuthUserSetting, objV32AuthUserSetting)
        End Function

        ''' <summary>
        ''' Converts the user type counter. The ByRef destination follows the same rule as
        ''' ConvertAuthUserSetting.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal objV40UserTypeCounter As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef objV32UserTypeCounter As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertTypeCounter(objV40UserTypeCounter, objV32UserTypeCounter)
        End Function

        ''' <summary>
        ''' Converts the user size counter. Its ByRef destination and unaltered return value work as
        ''' in the other parameter converters.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal objV40UserSizeCounter As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef objV32UserSizeCounter As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertSizeCounter(objV40UserSizeCounter, objV32UserSizeCounter)
        End Function

    End Class
End Namespace
