
' Converts V3.1 CUser data to V3.4 with two nested calls per method. The inner DataConvertV40 call
' produces V4.0 objects that pass straight into the outer DataConvertV34 call and are not stored
' here. Only the outer call gets the caller's destination and start index, so the returned values
' always come from the V40toV34 step.
Namespace V31toV34.UserAuth
    ''' <summary>
    ''' V3.1 data reaches V3.4 through V4.0: the V31toV40 step, then this part's V40toV34 step.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Runs the full list through V31toV40 first, then hands the resulting V4.0 collection to
        ''' V40toV34, whose result is returned.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V31toV40.UserAuth.CUser.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' No V4.0 MoveCollection is used. The whole list is first built into a V4.0 collection,
        ''' and only the V40toV34 move gets destList and intStartIndex; that move's integer result
        ''' is returned.
        ''' </summary>
        Public Shared Function MoveCollection( ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V31toV40.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal, so the caller's variable keeps its reference. The converted user comes
        ''' back as the return value.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.UserAuth.CUserInfo, dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V31toV40.UserAuth.CUser.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' The V3.1 setting goes to V31toV40 with Nothing as its target. That result and the
        ''' caller's ByRef objV34AuthUserSetting then go to V40toV34.
        ''' </summary>
        Public Overloads Shared Function ConvertAuthUserSetting( ByVal objV31AuthUserSetting As v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, ByRef objV34AuthUserSetting As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V31toV40.UserAuth.CUser.ConvertAuthUserSetting(objV31AuthUserSetting, Nothing), objV34AuthUserSetting)
        End Function

        ''' <summary>
        ''' Both steps call their CUser counter converters, not the CTrack ones that take the same
        ''' parameter types in this assembly.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter( ByVal objV31UserTypeCounter As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef objV34UserTypeCounter As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V31toV40.UserAuth.CUser.ConvertTypeCounter(objV31UserTypeCounter, Nothing), objV34UserTypeCounter)
        End Function

        ''' <summary>
        ''' Follows ConvertTypeCounter: Nothing goes into the V4.0 step, and the caller's ByRef
        ''' target goes into the V40toV34 step.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter( ByVal objV31UserSizeCounter As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef objV34UserSizeCounter As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V31toV40.UserAuth.CUser.ConvertSizeCounter(objV31UserSizeCounter, Nothing), objV34UserSizeCounter)
        End Function
    End Class
End Namespace
