' Converts V40 user data to V31: a user collection, one user entry, authenticated user settings,
' and the type and size counters. Each method is a single expression that converts the input to
' V32 with this component's V40toV32 CUser and passes the result to the same-named v3 V32toV31
' CUser method. Nothing is stored in the class between calls.
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V40toV31.UserAuth
    ''' <summary>
    ''' V4.0 data reaches V3.1 through V3.2: this part's V40toV32 step, then the v3 DataConvertV32 V32toV31 step.
    ''' </summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection) As DataObjectV31.Device.UserAuth.CUserInfoCollection
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' Filling existing slots is left to the V31 MoveCollection. The full source is first
        ''' converted to a V32 list by CreateCollection, then placed into destList from
        ''' intStartIndex by the V31 rules. The returned Integer is that step's count.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV31.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Because dest is ByVal, a new object the V31 step might create is visible only through
        ''' the returned value, never through the caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV31.Device.UserAuth.CUserInfo) As DataObjectV31.Device.UserAuth.CUserInfo
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' The V32 conversion starts from Nothing, not from an existing object. Only the V31 half
        ''' receives objV31AuthUserSetting, by reference.
        ''' </summary>
        Public Shared Overloads Function ConvertAuthUserSetting(ByVal objV40AuthUserSetting As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, ByRef objV31AuthUserSetting As DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertAuthUserSetting(objV40AuthUserSetting, Nothing), objV31AuthUserSetting)
        End Function

        Public Shared Overloads Function ConvertTypeCounter(ByVal objV40UserTypeCounter As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef objV31UserTypeCounter As DataObjectV31.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV31.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertTypeCounter(objV40UserTypeCounter, Nothing), objV31UserTypeCounter)
        End Function

        Public Shared Overloads Function ConvertSizeCounter(ByVal objV40UserSizeCounter As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef objV31UserSizeCounter As DataObjectV31.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV31.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertSizeCounter(objV40UserSizeCounter, Nothing), objV31UserSizeCounter)
        End Function
    End Class
End Namespace
