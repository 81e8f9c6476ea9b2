' Converts V23 user data to V4.01 in three steps, covering user collections, single users, their
' authentication settings and their type and size counters. Unlike the other V23 converters here,
' which go straight from V23 to V4.0, these pass through V3.0 objects first. Each item method
' makes a fresh V3.0 object and a fresh V4.0 object as intermediates. The caller's destination
' reaches only the final V40toV401 step.
Imports Src = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports Own = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V40toV401
Imports ToV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports ToV30Obj = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40
Imports ToV40Obj = DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V23toV401.UserAuth
    ''' <summary>V23 users to V4.01 through V23toV30, V30toV40, then V40toV401.</summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As Src.UserAuth.CUserInfoCollection) As V401.UserAuth.CUserInfoCollection
            ' The source list is fully converted to V3.0, then to V4.0, before the V4.01 step
            ' builds the result.
            Return Own.UserAuth.CUser.CreateCollection(ToV40.UserAuth.CUser.CreateCollection(ToV30.UserAuth.CUser.CreateCollection(sourceList)))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As Src.UserAuth.CUserInfoCollection, ByRef destList As V401.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Both intermediate collections are built in full before anything is written into
            ' destList from intStartIndex. The Integer returned comes from the V40toV401
            ' MoveCollection unchanged.
            Return Own.UserAuth.CUser.MoveCollection(ToV40.UserAuth.CUser.CreateCollection(ToV30.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As Src.UserAuth.CUserInfo, ByVal dest As V401.UserAuth.CUserInfo) As V401.UserAuth.CUserInfo
            ' Reading inside out: the V3.0 user comes first, then the V4.0 user, then the V4.01
            ' step fills dest. Because dest is ByVal, the caller should use the return value.
            Return Own.UserAuth.CUser.ConvertItem(ToV40.UserAuth.CUser.ConvertItem(ToV30.UserAuth.CUser.ConvertItem(source, New ToV30Obj.UserAuth.CUserInfo), New ToV40Obj.UserAuth.CUserInfo), dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As Src.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V401.UserAuth.Parameter.CAuthUserSetting) As V401.UserAuth.Parameter.CAuthUserSetting
            ' The per-user authentication setting runs through the same three steps, with its own
            ' new V3.0 and V4.0 objects.
            Return Own.UserAuth.CUser.ConvertAuthUserSetting(ToV40.UserAuth.CUser.ConvertAuthUserSetting(ToV30.UserAuth.CUser.ConvertAuthUserSetting(source, New ToV30Obj.UserAuth.Parameter.CAuthUserSetting), New ToV40Obj.UserAuth.Parameter.CAuthUserSetting), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As Src.UserAuth.Parameter.CTypeCounter, ByRef dest As V401.UserAuth.Parameter.CTypeCounter) As V401.UserAuth.Parameter.CTypeCounter
            ' Type and size counters convert on their own, with two new intermediates on every
            ' call.
            Return Own.UserAuth.CUser.ConvertTypeCounter(ToV40.UserAuth.CUser.ConvertTypeCounter(ToV30.UserAuth.CUser.ConvertTypeCounter(source, New ToV30Obj.UserAuth.Parameter.CTypeCounter), New ToV40Obj.UserAuth.Parameter.CTypeCounter), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As Src.UserAuth.Parameter.CSizeCounter, ByRef dest As V401.UserAuth.Parameter.CSizeCounter) As V401.UserAuth.Parameter.CSizeCounter
            Return Own.UserAuth.CUser.ConvertSizeCounter(ToV40.UserAuth.CUser.ConvertSizeCounter(ToV30.UserAuth.CUser.ConvertSizeCounter(source, New ToV30Obj.UserAuth.Parameter.CSizeCounter), New ToV40Obj.UserAuth.Parameter.CSizeCounter), dest)
        End Function

    End Class
End Namespace
