' Converts V20 user data to V4.01: user collections, single users, their authentication settings
' and their type and size counters. Each method runs the V20toV40 converter into a fresh V4.0
' object or collection. It then gives that result, along with any destination the caller passed,
' to the V40toV401 converter. The collection methods convert the whole source list before the
' V4.01 step sees any of it.
Imports Src = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports Own = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V40toV401
Imports First = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V20toV40
Imports FirstObj = DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V20toV401.UserAuth
    ''' <summary>V20 users to V4.01 through V20toV40, then V40toV401.</summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As Src.UserAuth.CUserInfoCollection) As V401.UserAuth.CUserInfoCollection
            Return Own.UserAuth.CUser.CreateCollection(First.UserAuth.CUser.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As Src.UserAuth.CUserInfoCollection, ByRef destList As V401.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Unlike CreateCollection, this writes into the caller's destList starting at
            ' intStartIndex through the V40toV401 MoveCollection. The Integer it returns comes
            ' from that call unchanged.
            Return Own.UserAuth.CUser.MoveCollection(First.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As Src.UserAuth.CUserInfo, ByVal dest As V401.UserAuth.CUserInfo) As V401.UserAuth.CUserInfo
            ' dest is passed ByVal, so the caller should take the converted user from the return
            ' value.
            Return Own.UserAuth.CUser.ConvertItem(First.UserAuth.CUser.ConvertItem(source, New FirstObj.UserAuth.CUserInfo), dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As Src.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V401.UserAuth.Parameter.CAuthUserSetting) As V401.UserAuth.Parameter.CAuthUserSetting
            ' The per-user authentication setting converts on its own, without a whole user
            ' object.
            Return Own.UserAuth.CUser.ConvertAuthUserSetting(First.UserAuth.CUser.ConvertAuthUserSetting(source, New FirstObj.UserAuth.Parameter.CAuthUserSetting), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As Src.UserAuth.Parameter.CTypeCounter, ByRef dest As V401.UserAuth.Parameter.CTypeCounter) As V401.UserAuth.Parameter.CTypeCounter
            Return Own.UserAuth.CUser.ConvertTypeCounter(First.UserAuth.CUser.ConvertTypeCounter(source, New FirstObj.UserAuth.Parameter.CTypeCounter), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As Src.UserAuth.Parameter.CSizeCounter, ByRef dest As V401.UserAuth.Parameter.CSizeCounter) As V401.UserAuth.Parameter.CSizeCounter
            ' The counters follow the same pattern, with a new V4.0 intermediate on every call.
            Return Own.UserAuth.CUser.ConvertSizeCounter(First.UserAuth.CUser.ConvertSizeCounter(source, New FirstObj.UserAuth.Parameter.CSizeCounter), dest)
        End Function

    End Class
End Namespace
