' Converts V42 user records and user-auth settings, with their type and size counters, into V23
' form through V30. Every method pairs a V42-to-V30 call with a V30-to-V23 call and hands over
' only the V30 intermediate, so a field V30 does not model is lost on the way. The class keeps no
' state.
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports V30toV23UserAuth = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth

Namespace V42toV23.UserAuth

    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As V42.CUserInfoCollection) As V23.CUserInfoCollection
            Dim v30Collection As V30.CUserInfoCollection
            v30Collection = V42toV30.UserAuth.CUser.CreateCollection(sourceList)
            Return V30toV23UserAuth.CUser.CreateCollection(v30Collection)
        End Function
        ''' <summary>
        ''' The source is first turned into a new V30 collection by CreateCollection. Only the final
        ''' step moves entries into destList, starting at intStartIndex, and its Integer result is
        ''' returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V42.CUserInfoCollection, ByRef destList As V23.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim v30Collection As V30.CUserInfoCollection
            v30Collection = V42toV30.UserAuth.CUser.CreateCollection(sourceList)
            Return V30toV23UserAuth.CUser.MoveCollection(v30Collection, destList, intStartIndex)
        End Function
        Public Shared Function ConvertItem(ByVal source As V42.CUserInfo, ByVal dest As V23.CUserInfo) As V23.CUserInfo
            Dim v30UserInfo As V30.CUserInfo
            ' Nothing is passed as the V30 target, so the item is converted into a fresh
            ' intermediate. Because dest is ByVal, any replacement made by the second step reaches
            ' the caller only as the return value.
            v30UserInfo = V42toV30.UserAuth.CUser.ConvertItem(source, Nothing)
            Return V30toV23UserAuth.CUser.ConvertItem(v30UserInfo, dest)
        End Function


        Public Shared Function ConvertAuthUserSetting(ByVal source As V42.Parameter.CAuthUserSetting, ByRef dest As V23.Parameter.CAuthUserSetting) As V23.Parameter.CAuthUserSetting
            Dim v30AuthUserSetting As V30.Parameter.CAuthUserSetting = Nothing
            ' The ByRef dest lets the V30-to-V23 step create or swap the caller's setting object.
            ' Both counter converters below follow the same pattern.
            v30AuthUserSetting = V42toV30.UserAuth.CUser.ConvertAuthUserSetting(source, v30AuthUserSetting)
            Return V30toV23UserAuth.CUser.ConvertAuthUserSetting(v30AuthUserSetting, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As V42.Parameter.CTypeCounter, ByRef dest As V23.Parameter.CTypeCounter) As V23.Parameter.CTypeCounter
            Dim v30TypeCounter As V30.Parameter.CTypeCounter = Nothing
            v30TypeCounter = V42toV30.UserAuth.CUser.ConvertTypeCounter(source, v30TypeCounter)
            Return V30toV23UserAuth.CUser.ConvertTypeCounter(v30TypeCounter, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As V42.Parameter.CSizeCounter, ByRef dest As V23.Parameter.CSizeCounter) As V23.Parameter.CSizeCounter
            Dim v30SizeCounter As V30.Parameter.CSizeCounter = Nothing
            v30SizeCounter = V42toV30.UserAuth.CUser.ConvertSizeCounter(source, v30SizeCounter)
            Return V30toV23UserAuth.CUser.ConvertSizeCounter(v30SizeCounter, dest)
        End Function

    End Class
End Namespace
