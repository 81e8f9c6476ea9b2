' Converts V3.2 user-authentication data into V2.3 objects by passing each call straight to
' DataConvertV32.UnityToUnity.V32toV23.UserAuth.CUser. The data covered is user info collections,
' single users, and their auth-user, type-counter and size-counter parameters. CreateCollection
' works from the source only, while MoveCollection writes into a collection the caller hands in.
' Option Strict On keeps the return types exact.
Option Strict On

Imports V32UserAuth = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports V23UserAuth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports ConvertV32UserAuth = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV23.UserAuth
Namespace V32toV23.UserAuth

Public Class CUser
    ''' <summary>
    '''V2.3への変換
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As V32UserAuth.CUserInfoCollection) As V23UserAuth.CUserInfoCollection
        Return ConvertV32UserAuth.CUser.CreateCollection(sourceList)
    End Function

    ''' <summary>
    '''V2.3への変換
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V32UserAuth.CUserInfoCollection, _
                            ByRef destList As V23UserAuth.CUserInfoCollection, _
                             ByVal intStartIndex As Integer) As Integer

        ' destList is forwarded by reference, and the count the delegate returns comes back
        ' unchanged. intStartIndex is passed on without any check.
        Return ConvertV32UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>
    '''V2.3への変換
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V32UserAuth.CUserInfo, ByVal dest As V23UserAuth.CUserInfo) As V23UserAuth.CUserInfo
        ' dest is ByVal, unlike the parameter converters below. The delegate may alter the object
        ' dest refers to, but a new object can reach the caller only as the return value.
        Return ConvertV32UserAuth.CUser.ConvertItem(source, dest)

    End Function

    ''' <summary>
    '''V2.3への変換
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As V32UserAuth.Parameter.CAuthUserSetting, ByRef dest As V23UserAuth.Parameter.CAuthUserSetting) As V23UserAuth.Parameter.CAuthUserSetting
        ' dest is ByRef, so a replacement object the delegate assigns through a ByRef parameter
        ' also lands in the caller's variable.
        Return ConvertV32UserAuth.CUser.ConvertAuthUserSetting(source, dest)
    End Function

    ''' <summary>
    '''V2.3への変換
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V32UserAuth.Parameter.CTypeCounter, ByRef dest As V23UserAuth.Parameter.CTypeCounter) As V23UserAuth.Parameter.CTypeCounter
        ' Same by-reference pass-through as ConvertAuthUserSetting, for the type counter.
        Return ConvertV32UserAuth.CUser.ConvertTypeCounter(source, dest)

    End Function

    ''' <summary>
    '''V2.3への変換
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V32UserAuth.Parameter.CSizeCounter, ByRef dest As V23UserAuth.Parameter.CSizeCounter) As V23UserAuth.Parameter.CSizeCounter

        ' Same by-reference pass-through, for the size counter; nothing is validated first.
        Return ConvertV32UserAuth.CUser.ConvertSizeCounter(source, dest)

    End Function

End Class
End Namespace
