' Moves V3.2 user records to V3.4 through the V4.0 shapes. Each member converts with the V32toV40
' CUser in DataConvertV40 and hands the V4.0 result to the V40toV34 CUser in DataConvertV34. The
' intermediate objects are never stored, no state is kept between calls, and exceptions from
' either step pass through to the caller.
Imports DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V32toV34.Common

Namespace V32toV34.UserAuth
    ''' <summary>
    ''' V3.2 data reaches V3.4 through V4.0: the V32toV40 step, then this part's V40toV34 step.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' The V3.4 collection returned is built from a V4.0 collection that is created first and
        ''' then discarded.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CUser.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' All of sourceList is converted up front. Only then does the V40toV34 MoveCollection
        ''' place it into destList starting at intStartIndex; an index of 4 is passed as 4, and its
        ''' returned count is passed back.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' The first step gets Nothing and must build the V4.0 user itself. Because dest is ByVal,
        ''' a replacement made by the second step is visible only in the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CUser.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' objV34AuthUserSetting is the only destination the caller controls; the V4.0 step always
        ''' starts from Nothing.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal objV32AuthUserSetting As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, ByRef objV34AuthUserSetting As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CUser.ConvertAuthUserSetting(objV32AuthUserSetting, Nothing), objV34AuthUserSetting)
        End Function

        ''' <summary>
        ''' Type and size counters follow the same two-step route, each with its own ByRef V3.4
        ''' destination.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal objV32UserTypeCounter As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef objV34UserTypeCounter As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CUser.ConvertTypeCounter(objV32UserTypeCounter, Nothing), objV34UserTypeCounter)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal objV32UserSizeCounter As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef objV34UserSizeCounter As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CUser.ConvertSizeCounter(objV32UserSizeCounter, Nothing), objV34UserSizeCounter)
        End Function
    End Class
End Namespace
