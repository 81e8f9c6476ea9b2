
' Converts V40 user-authentication user data to the V322 model: user-info collections, single
' users, and the auth-user-setting, type-counter and size-counter parameters. Each method hands
' its arguments unchanged to the same-named DataConvertV322 V40toV322 converter and returns that
' result. No logic or state lives here, so empty, Nothing or out-of-range input behaves as the
' delegate makes it.
Namespace V40toV322.UserAuth
    ''' <summary>
    ''' Forwards to the v4 DataConvertV322 class of the same name.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Only the source list goes in; the V322 collection returned is produced by the delegate.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection) As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' Takes a ByRef destination and a start index and returns an Integer. The delegate decides
        ''' how the index is used and what the number means.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, ByRef destList As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal, so the caller's reference cannot be replaced by this call. Only the
        ''' returned object and changes to dest's members reach the caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo, ByVal dest As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo) As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' ByRef destination: the caller's variable is replaced only if the delegate also takes it
        ''' ByRef and assigns it.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal objV40AuthUserSetting As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, ByRef objV322AuthUserSetting As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting) As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CUser.ConvertAuthUserSetting(objV40AuthUserSetting, objV322AuthUserSetting)
        End Function

        ''' <summary>
        ''' Type-counter counterpart, with the same ByRef handover of the V322 destination.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal objV40UserTypeCounter As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef objV322UserTypeCounter As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CUser.ConvertTypeCounter(objV40UserTypeCounter, objV322UserTypeCounter)
        End Function

        ''' <summary>
        ''' Size-counter counterpart, again passing the V322 destination ByRef.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal objV40UserSizeCounter As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef objV322UserSizeCounter As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CUser.ConvertSizeCounter(objV40UserSizeCounter, objV322UserSizeCounter)
        End Function

    End Class
End Namespace
