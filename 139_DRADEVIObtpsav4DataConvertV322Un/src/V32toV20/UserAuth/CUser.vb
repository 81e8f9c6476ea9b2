' Converts V3.2 user-authentication data into V2.0 data objects by passing each call straight to
' DataConvertV32.UnityToUnity.V32toV20.UserAuth.CUser. The data covered is the user info
' collection, single user entries, and their auth-user, type-counter and size-counter parameters.
' CreateCollection works from the source alone, while MoveCollection writes into a collection the
' caller supplies. No state is shared between the methods.
Imports V32UserAuth = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports V20UserAuth = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports ConvertV32UserAuth = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.UserAuth
Namespace V32toV20.UserAuth

Public Class CUser
    ''' <summary>
    '''V2.0への変換
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As V32UserAuth.CUserInfoCollection) As V20UserAuth.CUserInfoCollection
        Return ConvertV32UserAuth.CUser.CreateCollection(sourceList)
    End Function

    ''' <summary>
    '''V2.0への変換
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V32UserAuth.CUserInfoCollection, _
                            ByRef destList As V20UserAuth.CUserInfoCollection, _
                             ByVal intStartIndex As Integer) As Integer

        ' destList goes on by reference, and the Integer the delegate returns is handed back
        ' unchanged. intStartIndex is not checked here, so its allowed range is whatever the
        ' delegate accepts.
        Return ConvertV32UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>
    '''V2.0への変換
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V32UserAuth.CUserInfo, ByVal dest As V20UserAuth.CUserInfo) As V20UserAuth.CUserInfo
        ' Unlike the parameter converters, dest is taken ByVal here. The delegate can change the
        ' object dest points to, but it cannot swap in a new object for the caller's variable; a
        ' new object reaches the caller only through the return value.
        Return ConvertV32UserAuth.CUser.ConvertItem(source, dest)
    End Function

    ''' <summary>
    '''V2.0への変換
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As V32UserAuth.Parameter.CAuthUserSetting, ByRef dest As V20UserAuth.Parameter.CAuthUserSetting) As V20UserAuth.Parameter.CAuthUserSetting
        ' dest is ByRef, so a replacement object the delegate stores through a ByRef parameter
        ' also reaches the caller.
        Return ConvertV32UserAuth.CUser.ConvertAuthUserSetting(source, dest)
    End Function

    ''' <summary>
    '''V2.0への変換
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V32UserAuth.Parameter.CTypeCounter, ByRef dest As V20UserAuth.Parameter.CTypeCounter) As V20UserAuth.Parameter.CTypeCounter
        ' Same by-reference pass-through as ConvertAuthUserSetting, for the type counter.
        Return ConvertV32UserAuth.CUser.ConvertTypeCounter(source, dest)
    End Function

    ''' <summary>
    '''V2.0への変換
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V32UserAuth.Parameter.CSizeCounter, ByRef dest As V20UserAuth.Parameter.CSizeCounter) As V20UserAuth.Parameter.CSizeCounter
        ' Same by-reference pass-through, for the size counter; nothing is validated before the
        ' call.
        Return ConvertV32UserAuth.CUser.ConvertSizeCounter(source, dest)
    End Function

End Class
End Namespace
