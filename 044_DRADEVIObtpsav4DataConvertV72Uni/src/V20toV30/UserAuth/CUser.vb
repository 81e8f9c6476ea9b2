' Converts user-information collections, single user entries, authenticated-user settings, and
' type and size counters from the v2 model to the V30 model. Each method feeds the v2 input to the
' V20toV23 converter. The object it returns goes to the matching V23toV30 converter, together with
' the caller's destination where there is one, and that converter's result is returned. The
' methods share no state.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Namespace V20toV30.UserAuth
    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
        End Function
        ''' <summary>
        ''' The source is first copied into a new V23 collection by CreateCollection. Only the
        ''' second step works on destList, using intStartIndex, and its Integer result is returned
        ''' unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
        End Function
        ''' <summary>
        ''' dest is taken ByVal, so if the inner converter substitutes another object, the caller's
        ''' variable does not see it; rely on the returned CUserInfo.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo) As CUserInfo
            ' The typed Nothing gives the intermediate argument the V23 CUserInfo type without a
            ' local variable. Because it is an expression, anything the V23 step could write back
            ' through it is dropped, and only the returned object moves on.
            Return DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, CType(Nothing, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo)), dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting) As CAuthUserSetting
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim objAuthUserSetting As CAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, objV23), dest)

            Return objAuthUserSetting
        End Function
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim objCounter As CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, objV23), dest)

            Return objCounter
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim objCounter As CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, objV23), dest)

            Return objCounter
        End Function
    End Class
End Namespace
