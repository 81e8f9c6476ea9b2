' Converts V4.01 user information to V23: user collections, single users, authentication user
' settings, and type and size counters. Every method converts to V4.0 with V401toV40, into a new
' object or collection. It hands that to the V40toV23 method of the same name and returns its
' result.
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports Dst = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports Own = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40
Imports Last = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23

Namespace V401toV23.UserAuth
    ''' <summary>V4.01 users to V23 through V4.0.</summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As V401.UserAuth.CUserInfoCollection) As Dst.UserAuth.CUserInfoCollection
            Return Last.UserAuth.CUser.CreateCollection(Own.UserAuth.CUser.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As V401.UserAuth.CUserInfoCollection, ByRef destList As Dst.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Moving first builds a complete V4.0 copy of sourceList with CreateCollection.
            ' destList and intStartIndex are used only by the second stage, whose integer result
            ' is returned.
            Return Last.UserAuth.CUser.MoveCollection(Own.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As V401.UserAuth.CUserInfo, ByVal dest As Dst.UserAuth.CUserInfo) As Dst.UserAuth.CUserInfo
            ' Unlike the counter methods, dest is ByVal here, so use the returned object, since a
            ' replaced dest does not flow back to the caller's variable.
            Return Last.UserAuth.CUser.ConvertItem(Own.UserAuth.CUser.ConvertItem(source, New V40.UserAuth.CUserInfo), dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As V401.UserAuth.Parameter.CAuthUserSetting, ByRef dest As Dst.UserAuth.Parameter.CAuthUserSetting) As Dst.UserAuth.Parameter.CAuthUserSetting
            ' The fresh V4.0 setting object keeps the caller's dest out of the first hop.
            Return Last.UserAuth.CUser.ConvertAuthUserSetting(Own.UserAuth.CUser.ConvertAuthUserSetting(source, New V40.UserAuth.Parameter.CAuthUserSetting), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As V401.UserAuth.Parameter.CTypeCounter, ByRef dest As Dst.UserAuth.Parameter.CTypeCounter) As Dst.UserAuth.Parameter.CTypeCounter
            Return Last.UserAuth.CUser.ConvertTypeCounter(Own.UserAuth.CUser.ConvertTypeCounter(source, New V40.UserAuth.Parameter.CTypeCounter), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As V401.UserAuth.Parameter.CSizeCounter, ByRef dest As Dst.UserAuth.Parameter.CSizeCounter) As Dst.UserAuth.Parameter.CSizeCounter
            Return Last.UserAuth.CUser.ConvertSizeCounter(Own.UserAuth.CUser.ConvertSizeCounter(source, New V40.UserAuth.Parameter.CSizeCounter), dest)
        End Function

    End Class
End Namespace
