' Converts V322 user records to V40, either as collections or one by one, together with each
' user's auth setting, type counter and size counter. Every method is a pass-through to the
' same-named method in the UnityToUnity V322toV40 UserAuth CUser class and shares no state.
' ConvertItem is the only one that takes dest by value, so its result must be read from the return
' value.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V322toV40.UserAuth
    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As V322.Device.UserAuth.CUserInfoCollection) As V40.Device.UserAuth.CUserInfoCollection
            Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CUser.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' destList is ByRef, so a collection assigned by the delegated call replaces the caller's
        ''' variable. The integer comes back unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V322.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As V40.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex))
        End Function

        ''' <summary>
        ''' Because dest is ByVal, the caller's variable cannot be rebound by the delegated call.
        ''' Rely on the returned user object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V322.Device.UserAuth.CUserInfo, ByVal dest As V40.Device.UserAuth.CUserInfo) As V40.Device.UserAuth.CUserInfo
            Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CUser.ConvertItem(source, dest))
        End Function

        ''' <summary>
        ''' Converts a user's auth parameter. dest is ByRef, and the converted object is also
        ''' returned.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V322.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As V40.Device.UserAuth.Parameter.CAuthUserSetting) As V40.Device.UserAuth.Parameter.CAuthUserSetting
            Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CUser.ConvertAuthUserSetting(source, dest))
        End Function

        ''' <summary>
        ''' Converts the user's type counter. dest is ByRef and may be replaced.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V322.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As V40.Device.UserAuth.Parameter.CTypeCounter) As V40.Device.UserAuth.Parameter.CTypeCounter
            Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CUser.ConvertTypeCounter(source, dest))
        End Function

        ''' <summary>
        ''' Converts the user's size counter. dest is ByRef and the converted object is returned.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V322.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As V40.Device.UserAuth.Parameter.CSizeCounter) As V40.Device.UserAuth.Parameter.CSizeCounter
            Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CUser.ConvertSizeCounter(source, dest))
        End Function

    End Class

End Namespace
