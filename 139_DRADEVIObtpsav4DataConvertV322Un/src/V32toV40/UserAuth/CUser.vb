' Passes V3.2 user-authentication data (user lists, single users, auth-user settings, and type and
' size counters) to the matching DataConvertV40 V32toV40 library converter. Each method hands back
' the V4.0 object that converter returns. No method checks or changes its arguments, so null,
' empty or out-of-range input behaves exactly as it does in the library. The methods share no
' state and need no order of calls.
Option Strict On
Imports v32Object = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports v40Object = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth

Namespace V32toV40.UserAuth
    Public Class CUser
#Region "Public Function"
        ''' <summary>
        ''' Create Collection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v32Object.CUserInfoCollection) As v40Object.CUserInfoCollection
            ' The call is qualified from DataConvertV40 down to the library class, because a bare
            ' CUser.CreateCollection inside this class would bind to this same method and call
            ' itself without end.
            Dim destList As v40Object.CUserInfoCollection = DataConvertV40.UnityToUnity.V32toV40.UserAuth.CUser.CreateCollection(sourceList)
            Return destList
        End Function

        ''' <summary>
        ''' Move Collection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v32Object.CUserInfoCollection, ByRef destList As v40Object.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' intStartIndex goes through unchanged and destList is taken ByRef from the caller, so
            ' a replacement made through a ByRef library parameter reaches the caller's variable;
            ' the Integer result is returned just as the library gives it.
            Dim intIndex As Integer = DataConvertV40.UnityToUnity.V32toV40.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
            Return intIndex
        End Function

        ''' <summary>
        ''' Convert Item
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v32Object.CUserInfo, ByVal dest As v40Object.CUserInfo) As v40Object.CUserInfo
            ' dest is ByVal here, unlike the setting and counters below, so the caller's variable
            ' keeps its reference; only changes to that object's members show up there, and the
            ' converted item comes back through the return value.
            Dim objUserInfo As v40Object.CUserInfo = DataConvertV40.UnityToUnity.V32toV40.UserAuth.CUser.ConvertItem(source, dest)
            Return objUserInfo
        End Function

        ''' <summary>
        ''' Convert AuthUserSetting
        ''' </summary>
        ''' <param name="objV32AuthUserSetting"></param>
        ''' <param name="objV40AuthUserSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal objV32AuthUserSetting As v32Object.Parameter.CAuthUserSetting, ByRef objV40AuthUserSetting As v40Object.Parameter.CAuthUserSetting) As v40Object.Parameter.CAuthUserSetting
            ' objV40AuthUserSetting is ByRef, so after the call the caller's variable may hold a
            ' different object, not only a changed one.
            Dim objAuthUserSetting As v40Object.Parameter.CAuthUserSetting = DataConvertV40.UnityToUnity.V32toV40.UserAuth.CUser.ConvertAuthUserSetting(objV32AuthUserSetting, objV40AuthUserSetting)
            Return objAuthUserSetting
        End Function

        ''' <summary>
        ''' Cover Type Counter
        ''' </summary>
        ''' <param name="objV32UserTypeCounter"></param>
        ''' <param name="objV40UserTypeCounter"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal objV32UserTypeCounter As v32Object.Parameter.CTypeCounter, ByRef objV40UserTypeCounter As v40Object.Parameter.CTypeCounter) As v40Object.Parameter.CTypeCounter
            ' Goes to CUser's own counter converter in the library, not CTrack's, although CTrack
            ' takes the very same Parameter.CTypeCounter types.
            Dim objUserTypeCounter As v40Object.Parameter.CTypeCounter = DataConvertV40.UnityToUnity.V32toV40.UserAuth.CUser.ConvertTypeCounter(objV32UserTypeCounter, objV40UserTypeCounter)
            Return objUserTypeCounter
        End Function

        ''' <summary>
        ''' Cover Size Counter
        ''' </summary>
        ''' <param name="objV32UserSizeCounter"></param>
        ''' <param name="objV40UserSizeCounter"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal objV32UserSizeCounter As v32Object.Parameter.CSizeCounter, ByRef objV40UserSizeCounter As v40Object.Parameter.CSizeCounter) As v40Object.Parameter.CSizeCounter
            ' Same as the type counter: CUser's library method, with the destination taken ByRef.
            Dim objUserSizeCounter As v40Object.Parameter.CSizeCounter = DataConvertV40.UnityToUnity.V32toV40.UserAuth.CUser.ConvertSizeCounter(objV32UserSizeCounter, objV40UserSizeCounter)
            Return objUserSizeCounter
        End Function
#End Region
    End Class
End Namespace
