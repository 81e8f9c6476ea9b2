
' User items, their collection, and the auth-user setting, type-counter and size-counter
' parameters move from V3.1 to V4.0 by feeding each V31toV32 result into the matching V32toV40
' CUser call. The inner call always gets Nothing as its destination, and the outer call's result
' is returned as is.
Namespace V31toV40.UserAuth
    ''' <summary>
    ''' V3.1 data reaches V4.0 through V3.2: the v3 DataConvertV32 V31toV32 step, then this part's V32toV40 step.
    ''' </summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CUserInfoCollection) As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CUser.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' sourceList is converted whole to V3.2 with CreateCollection before the V32toV40
        ''' MoveCollection writes into destList from intStartIndex. Every source entry passes
        ''' through the first stage even if none is written, and the count comes from the second
        ''' stage.
        ''' </summary>
        Public Shared Function MoveCollection( ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, ByRef destList As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is implicitly ByVal, so a replacement made further down never reaches the caller's
        ''' variable. Use the returned CUserInfo.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.UserAuth.CUserInfo, dest As v4.DataObjectV40.Device.UserAuth.CUserInfo) As v4.DataObjectV40.Device.UserAuth.CUserInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CUser.ConvertItem(source, Nothing), dest)
        End Function

        Public Overloads Shared Function ConvertAuthUserSetting( ByVal objV31AuthUserSetting As v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, ByRef objV40AuthUserSetting As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting) As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CUser.ConvertAuthUserSetting(objV31AuthUserSetting, Nothing), objV40AuthUserSetting)
        End Function

        ''' <summary>
        ''' The same CTypeCounter and CSizeCounter types are also accepted by CTrack, but here both
        ''' stages are the CUser converters.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter( ByVal objV31UserTypeCounter As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef objV40UserTypeCounter As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CUser.ConvertTypeCounter(objV31UserTypeCounter, Nothing), objV40UserTypeCounter)
        End Function

        Public Overloads Shared Function ConvertSizeCounter( ByVal objV31UserSizeCounter As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef objV40UserSizeCounter As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CUser.ConvertSizeCounter(objV31UserSizeCounter, Nothing), objV40UserSizeCounter)
        End Function
    End Class
End Namespace
