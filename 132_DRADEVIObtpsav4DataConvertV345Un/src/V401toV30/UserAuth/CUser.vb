' Converts V4.01 user-authentication data to V3.0 in two steps, V401toV40 and then V40toV30.
' Unlike the V3.4.5 user chain, none of these steps takes a CAppOption. Item and parameter methods
' give the first step a new V4.0 object and the caller's dest to the second step.
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports Dst = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40
Imports ToV30 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30
Imports ToV40Obj = DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V401toV30.UserAuth
    ''' <summary>V4.01 to V3.0: User through V401toV40, V40toV30.</summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As Src.UserAuth.CUserInfoCollection) As Dst.UserAuth.CUserInfoCollection
            ' The V4.0 collection returned by the first step is the input of V40toV30.
            Return ToV30.UserAuth.CUser.CreateCollection(ToV40.UserAuth.CUser.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As Src.UserAuth.CUserInfoCollection, ByRef destList As Dst.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is touched only by the V3.0 step. The first step converts the whole source
            ' into a new V4.0 collection before anything is moved.
            Return ToV30.UserAuth.CUser.MoveCollection(ToV40.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal here, unlike the parameter converters below, so read the returned object
        ''' rather than relying on dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Src.UserAuth.CUserInfo, ByVal dest As Dst.UserAuth.CUserInfo) As Dst.UserAuth.CUserInfo
            Return ToV30.UserAuth.CUser.ConvertItem(ToV40.UserAuth.CUser.ConvertItem(source, New ToV40Obj.UserAuth.CUserInfo), dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As Src.UserAuth.Parameter.CAuthUserSetting, ByRef dest As Dst.UserAuth.Parameter.CAuthUserSetting) As Dst.UserAuth.Parameter.CAuthUserSetting
            ' The new V4.0 CAuthUserSetting holds the intermediate result and is not returned.
            Return ToV30.UserAuth.CUser.ConvertAuthUserSetting(ToV40.UserAuth.CUser.ConvertAuthUserSetting(source, New ToV40Obj.UserAuth.Parameter.CAuthUserSetting), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As Src.UserAuth.Parameter.CTypeCounter, ByRef dest As Dst.UserAuth.Parameter.CTypeCounter) As Dst.UserAuth.Parameter.CTypeCounter
            ' The type and size counters follow the same two-step pattern through CUser's
            ' converters.
            Return ToV30.UserAuth.CUser.ConvertTypeCounter(ToV40.UserAuth.CUser.ConvertTypeCounter(source, New ToV40Obj.UserAuth.Parameter.CTypeCounter), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As Src.UserAuth.Parameter.CSizeCounter, ByRef dest As Dst.UserAuth.Parameter.CSizeCounter) As Dst.UserAuth.Parameter.CSizeCounter
            Return ToV30.UserAuth.CUser.ConvertSizeCounter(ToV40.UserAuth.CUser.ConvertSizeCounter(source, New ToV40Obj.UserAuth.Parameter.CSizeCounter), dest)
        End Function

    End Class
End Namespace
