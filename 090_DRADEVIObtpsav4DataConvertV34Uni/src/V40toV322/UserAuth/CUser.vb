' Converts V40 user information, its collections and its auth user setting, type counter and size
' counter parts to the V322 model. Every method forwards its arguments unchanged to the same-named
' method of DataConvertV322.UnityToUnity.V40toV322.UserAuth.CUser and returns that result. The
' V322 and V40 aliases only shorten the signatures, and no state is kept.
Imports DRADEVIO.bt.psa.v3
Imports V322UserAuth = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports V40UserAuth = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports V322Parameter = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports V40Parameter = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Common

Namespace V40toV322.UserAuth
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV322.
    ''' </summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As V40UserAuth.CUserInfoCollection) As V322UserAuth.CUserInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is ByRef, so a replacement list made by the converter reaches the caller. The
        ''' start index and the returned count pass through unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V40UserAuth.CUserInfoCollection, ByRef destList As V322UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal, so this call never replaces the caller's own variable. Code that passes
        ''' Nothing or expects a new object must use the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V40UserAuth.CUserInfo, ByVal dest As V322UserAuth.CUserInfo) As V322UserAuth.CUserInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' The settings and counter converters take their destination ByRef, so objects the
        ''' converter assigns there reach the caller.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal objV40AuthUserSetting As V40Parameter.CAuthUserSetting, ByRef objV322AuthUserSetting As V322Parameter.CAuthUserSetting) As V322Parameter.CAuthUserSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CUser.ConvertAuthUserSetting(objV40AuthUserSetting, objV322AuthUserSetting)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal objV40UserTypeCounter As V40Parameter.CTypeCounter, ByRef objV322UserTypeCounter As V322Parameter.CTypeCounter) As V322Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CUser.ConvertTypeCounter(objV40UserTypeCounter, objV322UserTypeCounter)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal objV40UserSizeCounter As V40Parameter.CSizeCounter, ByRef objV322UserSizeCounter As V322Parameter.CSizeCounter) As V322Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CUser.ConvertSizeCounter(objV40UserSizeCounter, objV322UserSizeCounter)
        End Function
    End Class
End Namespace
