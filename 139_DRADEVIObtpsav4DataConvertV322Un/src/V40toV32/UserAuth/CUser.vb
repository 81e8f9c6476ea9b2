' Gives V40-to-V32 conversions for user-authentication data through stateless shared functions,
' covering user collections, single users, auth user settings, type counters and size counters.
' Each one hands its arguments straight to the same-named function of the UnityToUnity CUser class
' and returns its result unchanged. Any change to how fields map belongs in that class, not here.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Namespace V40toV32.UserAuth
    ''' <summary>
    ''' The fully qualified target names below are required because this class is also called CUser;
    ''' shortening them would make each function call itself endlessly.
    ''' </summary>
    Public Class CUser


        Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection) As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection

            Return v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.CreateCollection(sourceList)

        End Function


        ''' <summary>
        ''' destList goes on ByRef, so the caller's collection variable may be replaced;
        ''' intStartIndex and the returned Integer are passed through as they are.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, ByRef destList As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            Return v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

        End Function


        ''' <summary>
        ''' dest is taken ByVal, so the callee cannot swap the caller's reference; use the returned
        ''' CUserInfo.
        ''' </summary>
        Public Shared Function ConvertItem( _
                            ByVal source As CUserInfo, _
                            ByVal dest As v3.DataObjectV32.Device.UserAuth.CUserInfo) As v3.DataObjectV32.Device.UserAuth.CUserInfo

            Return v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertItem(source, dest)

        End Function


        ''' <summary>
        ''' The V32 setting is forwarded ByRef, so after the call the caller's variable may point to
        ''' another object; the same holds for both counter functions below.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal objV40AuthUserSetting As CAuthUserSetting, ByRef objV32AuthUserSetting As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting) As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting

            Return v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertAuthUserSetting(objV40AuthUserSetting, objV32AuthUserSetting)

        End Function


        Public Shared Function ConvertTypeCounter(ByVal objV40UserTypeCounter As CTypeCounter, ByRef objV32UserTypeCounter As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

            Return v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertTypeCounter(objV40UserTypeCounter, objV32UserTypeCounter)

        End Function


        Public Shared Function ConvertSizeCounter(ByVal objV40UserSizeCounter As CSizeCounter, ByRef objV32UserSizeCounter As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

            Return v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertSizeCounter(objV40UserSizeCounter, objV32UserSizeCounter)

        End Function


    End Class
End Namespace
