' Converts V31 user-authentication data to V345 by nesting three stage converters, which run
' innermost first: V31toV40, then V40toV53, then V53toV345. Each call creates its own intermediate
' objects or collections, so calls share no state. The user and auth-setting methods create one
' CAppOption per call and give that same object to both later stages. The counter methods pass no
' option. If an inner stage throws, the later stages never run.
Imports Src = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V31toV40
Imports ToV53 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV53
Imports ToV345 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V53toV345
Imports ToV40Obj = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports ToV53Obj = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V31toV345.UserAuth
    ''' <summary>V31 to V3.4.5: User through V31toV40, V40toV53, V53toV345, with a default CAppOption for the V5.3 hub.</summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As Src.UserAuth.CUserInfoCollection) As Dst.UserAuth.CUserInfoCollection
            ' A new CAppOption with no properties set here; the same object goes to the V40toV53
            ' and V53toV345 steps, so both stages see identical options.
            Dim oAppOption As New AppOption.CAppOption
            Return ToV345.UserAuth.CUser.CreateCollection(ToV53.UserAuth.CUser.CreateCollection(ToV40.UserAuth.CUser.CreateCollection(sourceList), oAppOption), oAppOption)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As Src.UserAuth.CUserInfoCollection, ByRef destList As Dst.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim oAppOption As New AppOption.CAppOption
            ' Only the last hop moves items into destList starting at intStartIndex. The first two
            ' hops convert all of sourceList into intermediate collections. The Integer returned
            ' is whatever the V53toV345 MoveCollection returns.
            Return ToV345.UserAuth.CUser.MoveCollection(ToV53.UserAuth.CUser.CreateCollection(ToV40.UserAuth.CUser.CreateCollection(sourceList), oAppOption), destList, intStartIndex, oAppOption)
        End Function

        Public Shared Function ConvertItem(ByVal source As Src.UserAuth.CUserInfo, ByVal dest As Dst.UserAuth.CUserInfo) As Dst.UserAuth.CUserInfo
            Dim oAppOption As New AppOption.CAppOption
            ' The V40 and V53 targets are newly constructed objects; the caller supplies only
            ' dest, which the final step uses. dest is ByVal, so the caller's variable cannot be
            ' repointed here, and the result comes back as the return value.
            Return ToV345.UserAuth.CUser.ConvertItem(ToV53.UserAuth.CUser.ConvertItem(ToV40.UserAuth.CUser.ConvertItem(source, New ToV40Obj.UserAuth.CUserInfo), New ToV53Obj.UserAuth.CUserInfo, oAppOption), dest, oAppOption)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As Src.UserAuth.Parameter.CAuthUserSetting, ByRef dest As Dst.UserAuth.Parameter.CAuthUserSetting) As Dst.UserAuth.Parameter.CAuthUserSetting
            Dim oAppOption As New AppOption.CAppOption
            Return ToV345.UserAuth.CUser.ConvertAuthUserSetting(ToV53.UserAuth.CUser.ConvertAuthUserSetting(ToV40.UserAuth.CUser.ConvertAuthUserSetting(source, New ToV40Obj.UserAuth.Parameter.CAuthUserSetting), New ToV53Obj.UserAuth.Parameter.CAuthUserSetting, oAppOption), dest, oAppOption)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As Src.UserAuth.Parameter.CTypeCounter, ByRef dest As Dst.UserAuth.Parameter.CTypeCounter) As Dst.UserAuth.Parameter.CTypeCounter
            ' No CAppOption is used here: the counter stages are called with just a source and a
            ' destination.
            Return ToV345.UserAuth.CUser.ConvertTypeCounter(ToV53.UserAuth.CUser.ConvertTypeCounter(ToV40.UserAuth.CUser.ConvertTypeCounter(source, New ToV40Obj.UserAuth.Parameter.CTypeCounter), New ToV53Obj.UserAuth.Parameter.CTypeCounter), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As Src.UserAuth.Parameter.CSizeCounter, ByRef dest As Dst.UserAuth.Parameter.CSizeCounter) As Dst.UserAuth.Parameter.CSizeCounter
            Return ToV345.UserAuth.CUser.ConvertSizeCounter(ToV53.UserAuth.CUser.ConvertSizeCounter(ToV40.UserAuth.CUser.ConvertSizeCounter(source, New ToV40Obj.UserAuth.Parameter.CSizeCounter), New ToV53Obj.UserAuth.Parameter.CSizeCounter), dest)
        End Function

    End Class
End Namespace
