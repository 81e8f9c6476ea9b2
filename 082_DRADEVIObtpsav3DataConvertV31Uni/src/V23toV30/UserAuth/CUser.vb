' Forwards V2.3-to-V3.0 conversion of user records to the same-named CUser class in the
' DataConvertV30 UnityToUnity library, along with their authenticated-user settings and their type
' and size counters. No wrapper adds checks or transformation, so null handling, exceptions and
' results are exactly those of the underlying calls.
Namespace V23toV30.UserAuth
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As DataObjectV30.Device.UserAuth.CUserInfoCollection
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' The integer result and how intStartIndex is applied are defined by the underlying
        ''' MoveCollection. Because destList is ByRef, a new collection assigned by that method
        ''' reaches the caller only when its own parameter is ByRef too.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' With dest passed ByVal, a replacement object created downstream cannot flow back through
        ''' this parameter; use the return value as the converted user.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV30.Device.UserAuth.CUserInfo) As DataObjectV30.Device.UserAuth.CUserInfo
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' dest is ByRef here and in both counter wrappers below, so the caller's variable can be
        ''' replaced when the underlying method also takes it by reference.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                   ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
